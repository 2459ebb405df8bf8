' Holds one search hit as three strings: an ID, a display name and a type tag that
' ctlSearchResults matches to choose which show event to raise when the hit is clicked.
Imports System.Windows.Forms
Imports LormeNix.ExtMethods
Imports TelvaRaCommon

Public Class ResultItem
    Private mID As String
    Private mName As String
    Private mType As String

    Public Property ID As String
        Get
            Return mID
        End Get
        Set(value As String)
            mID = value
        End Set
    End Property
    Public Property Name As String
        Get
            Return mName
        End Get
        Set(value As String)
            mName = value
        End Set
    End Property
    Public Property Type As String
        Get
            Return mType
        End Get
        Set(value As String)
            mType = value
        End Set
    End Property
    ''' <summary>
    ''' All three values stay strings; numeric IDs are converted only when a show event is raised.
    ''' </summary>
    Public Sub New(id As String, name As String, type As String)
        Me.ID = id
        Me.Name = name
        Me.Type = type
    End Sub
End Class
