' Shows one search result as a clickable ID link, a name and an icon chosen by the result's type,
' and raises ItemClicked when the link is clicked. The result passed to the second constructor is
' stored in Item, and the click handler reads it from there.
Imports TelvaRaCommon

Public Class ctlSearchResultItem


	Public Event ItemClicked As EventHandler
	Private mItem As ResultItem


	''' <summary>
	''' This constructor leaves Item as Nothing until it is set.
	''' </summary>
	Public Sub New()
		DoubleBuffered = True
		InitializeComponent()
	End Sub

	Public Property Item As ResultItem
		Get
			Return mItem
		End Get
		Set(ByVal value As ResultItem)
			mItem = value
		End Set
	End Property

	Public Sub New(ByVal item As ResultItem, images As Windows.Forms.ImageList)
		InitializeComponent()

		lblID.Text = item.ID
		lblName.Text = item.Name
		' The result is kept so the link-click handler can pass it on.
		Me.Item = item
		' Matching is case-sensitive and unknown types leave the picture empty. The image list
		' needs at least six images.
		Select Case item.Type
			Case "Part"
				Me.image.Image = images.Images(0)

			Case "SalesOrder"
				Me.image.Image = images.Images(1)

			Case "MfgOrder"
				Me.image.Image = images.Images(2)

			Case "Material"
				Me.image.Image = images.Images(3)

			Case "Operation"
				Me.image.Image = images.Images(4)

			Case "Quality"
				Me.image.Image = images.Images(5)

		End Select
	End Sub

	Private Sub lblID_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblID.LinkClicked
		Try
			' The sender is the stored ResultItem, not this control. Any exception thrown by a
			' subscriber is caught and shown instead of leaving the click event.
			RaiseEvent ItemClicked(Item, EventArgs.Empty)
		Catch ex As Exception
			ErrHandler.ShowErr(ex, "")
		End Try
	End Sub
End Class
