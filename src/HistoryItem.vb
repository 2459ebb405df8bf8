' Pairs a view type with a key object of any type, storing both through plain properties with no
' validation or change notification.
Imports RKbaseControlLib.ctlView


Public Class HistoryItem
    Private mViewType As RKbaseControlLib.ctlView.Views
    ''' <summary>
    ''' Typed as Object, so any value, including Nothing, is stored as given, and callers must cast
    ''' it back themselves.
    ''' </summary>
    Private mKey As Object

    Public Property ViewType As RKbaseControlLib.ctlView.Views
        Get
            Return mViewType
        End Get
        Set(value As RKbaseControlLib.ctlView.Views)
            mViewType = value
        End Set
    End Property

    Public Property Key As Object
        Get
            Return mKey
        End Get
        Set(value As Object)
            mKey = value
        End Set
    End Property
End Class
