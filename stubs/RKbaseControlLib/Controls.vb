' Stand-ins for the framework's small controls: ImageLink (an image beside a link text) and ctlDatePeriod (a period
' chooser computing From/To from a period code), and the UI helper that embeds forms, binds combos and grids.
Imports System.ComponentModel
Imports RKbaseCommon

Namespace RKbaseControlLib
    <DefaultEvent("Clicked")>
    Public Class ImageLink
        Inherits UserControl
        Private ReadOnly mPicture As New PictureBox With {.Dock = DockStyle.Left, .Width = 20, .SizeMode = PictureBoxSizeMode.Zoom}
        Private ReadOnly mLink As New LinkLabel With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}

        Public Event Clicked(sender As Object, e As EventArgs)

        Public Sub New()
            Controls.Add(mLink)
            Controls.Add(mPicture)
            AddHandler mLink.LinkClicked, Sub() OnClick(EventArgs.Empty)
            AddHandler mPicture.Click, Sub() OnClick(EventArgs.Empty)
        End Sub

        Public Property Image As Image
            Get
                Return mPicture.Image
            End Get
            Set(value As Image)
                mPicture.Image = value
            End Set
        End Property

        Public Property LabelForeColor As Color
            Get
                Return mLink.LinkColor
            End Get
            Set(value As Color)
                mLink.LinkColor = value
            End Set
        End Property

        <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return mLink.Text
            End Get
            Set(value As String)
                mLink.Text = value
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent Clicked(Me, e)
        End Sub
    End Class

    Public Class ctlDatePeriod
        Inherits UserControl

        Public Enum DisplayModeEnum
            Both
        End Enum

        Private ReadOnly mPeriod As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 110}
        Private ReadOnly mFrom As New DateTimePicker With {.ShowCheckBox = True, .Format = DateTimePickerFormat.Short, .Width = 110}
        Private ReadOnly mTo As New DateTimePicker With {.ShowCheckBox = True, .Format = DateTimePickerFormat.Short, .Width = 110}
        Private Shared ReadOnly Codes As String() = {"", "tw", "tm"}
        Private mSetting As Boolean

        Public Event DateFromChanged(sender As Object, e As EventArgs)
        Public Event DateToChanged(sender As Object, e As EventArgs)

        Public Property DisplayMode As DisplayModeEnum
        Public Property WaitForDateToChange As Boolean

        Public Sub New()
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
            mPeriod.Items.AddRange({"All", "This Week", "This Month"})
            panel.Controls.AddRange({mPeriod, mFrom, mTo})
            Controls.Add(panel)
            AddHandler mPeriod.SelectionChangeCommitted, Sub() Init(Codes(mPeriod.SelectedIndex))
            AddHandler mFrom.ValueChanged, Sub() If Not mSetting Then RaiseEvent DateFromChanged(Me, EventArgs.Empty)
            AddHandler mTo.ValueChanged, Sub() If Not mSetting Then RaiseEvent DateToChanged(Me, EventArgs.Empty)
        End Sub

        Public Property PeriodControlWidth As Integer
            Get
                Return mPeriod.Width
            End Get
            Set(value As Integer)
                mPeriod.Width = value
            End Set
        End Property

        ''' <summary>Sets the period of the code: tw this week (from Monday), tm this month, "" open on both ends.</summary>
        Public Sub Init(periodCode As String)
            Dim today = Date.Today
            Dim first As Date = Date.MinValue
            Dim last As Date = Date.MinValue
            Select Case periodCode
                Case "tw"
                    first = today.AddDays(-((today.DayOfWeek + 6) Mod 7)) : last = first.AddDays(6)
                Case "tm"
                    first = New Date(today.Year, today.Month, 1) : last = first.AddMonths(1).AddDays(-1)
            End Select
            mPeriod.SelectedIndex = Math.Max(0, Array.IndexOf(Codes, periodCode))
            DateFrom = first
            DateTo = last
        End Sub

        ''' <summary>Date.MinValue means the period is open at this end.</summary>
        Public Property DateFrom As Date
            Get
                Return If(mFrom.Checked, mFrom.Value.Date, Date.MinValue)
            End Get
            Set(value As Date)
                If SetPicker(mFrom, value) Then RaiseEvent DateFromChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property DateTo As Date
            Get
                Return If(mTo.Checked, mTo.Value.Date, Date.MinValue)
            End Get
            Set(value As Date)
                If SetPicker(mTo, value) Then RaiseEvent DateToChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Sets the picker without its own event (Mono raises none for Checked); True when the date changed.</summary>
        Private Function SetPicker(picker As DateTimePicker, value As Date) As Boolean
            Dim old = If(picker.Checked, picker.Value.Date, Date.MinValue)
            mSetting = True
            If value <> Date.MinValue Then picker.Value = value
            picker.Checked = value <> Date.MinValue
            mSetting = False
            Return old <> value
        End Function
    End Class

    Public Class RKbaseUIHelper
        Public Enum KeyboardLayout
            EN
        End Enum

        Public Enum TitlePosition
            Top
        End Enum

        ''' <summary>Makes a form a borderless child that fills the cell or panel it is added to.</summary>
        Public Shared Sub PrepareEmbededForm(frm As Form)
            frm.TopLevel = False
            frm.FormBorderStyle = FormBorderStyle.None
            frm.Dock = DockStyle.Fill
            ' Under Mono an embedded form gets the window manager of internal windows when it is added to its parent,
            ' which maps and resizes it without end (stack overflow) once it is shrunk to nothing and grown again; a
            ' borderless one needs none. Mono also recreates the form's child windows then, and a docked list box takes its
            ' own default height again until the form is laid out anew.
            AddHandler frm.ParentChanged, Sub()
                                              GetType(Form).GetField("window_manager", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.SetValue(frm, Nothing)
                                              frm.PerformLayout()
                                          End Sub
        End Sub

        Public Shared Function CreateReport(name As String, Optional dataSource As DataSet = Nothing, Optional title As String = "", Optional conn As Object = Nothing, Optional destination As Integer = 0, Optional description As String = "", Optional params As CommonRes.RKbaseDictionary = Nothing, Optional nonErpFormatted As Boolean = False) As frmRep
            Dim rep As New frmRep With {.DataSource = dataSource, .Connection = conn, .NonERPFormatted = nonErpFormatted}
            rep.ItemProperties("Name") = name
            rep.ItemProperties("Title") = If(String.IsNullOrEmpty(title), If(String.IsNullOrEmpty(description), name, description), title)
            rep.ItemProperties("Destination") = destination
            If params IsNot Nothing Then
                For Each key In params.Keys
                    rep.ItemProperties(key) = params(key)
                Next
            End If
            Return rep
        End Function

        Public Shared Sub SetGridUI(grid As DataGridView, fontSize As Single, fontName As String)
            grid.Font = New Font(fontName, fontSize)
            grid.RowTemplate.Height = CInt(fontSize * 2) + 4
        End Sub

        Public Shared Sub BindComboBox(cbo As ComboBox, dt As DataTable, displayMember As String, valueMember As String, selectedValue As Object)
            cbo.DisplayMember = displayMember
            cbo.ValueMember = valueMember
            cbo.DataSource = dt
            If selectedValue IsNot Nothing Then cbo.SelectedValue = selectedValue
        End Sub

        ''' <summary>Puts a row with empty display and value members at the top of the table.</summary>
        Public Shared Function AddEmptyRow(dt As DataTable, displayMember As String, valueMember As String, display As Object, value As Object) As DataTable
            Dim row = dt.NewRow()
            row(displayMember) = If(display, DBNull.Value)
            row(valueMember) = If(value, DBNull.Value)
            dt.Rows.InsertAt(row, 0)
            Return dt
        End Function
    End Class
End Namespace

Namespace TelvaRaControlLib
    Public Class ImageLink
        Inherits RKbaseControlLib.ImageLink
    End Class

    Public Class TelvaRaUIHelper
        Inherits RKbaseControlLib.RKbaseUIHelper
    End Class
End Namespace
