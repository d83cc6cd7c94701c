' Stand-in for the Windows Common Controls ActiveX toolbar and image list (AxMSComctlLib.AxToolbar,
' AxMSComctlLib.AxImageList, MSComctlLib.Button), which cannot be had here. A panel of plain
' buttons with the members the program calls.
Imports System.ComponentModel

Namespace MSComctlLib
    Public Class Button
        Friend ReadOnly Control As New System.Windows.Forms.Button
        Friend ToolTip As ToolTip
        Private mToolTipText As String = ""

        Public Property Key As String

        Public Property Caption As String
            Get
                Return Control.Text
            End Get
            Set(ByVal value As String)
                Control.Text = value
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return mToolTipText
            End Get
            Set(ByVal value As String)
                mToolTipText = value
                If ToolTip IsNot Nothing Then ToolTip.SetToolTip(Control, value)
            End Set
        End Property
    End Class
End Namespace

Namespace AxMSComctlLib
    Public Class IToolbarEvents_ButtonClickEvent
        Public button As MSComctlLib.Button

        Public Sub New(ByVal button As MSComctlLib.Button)
            Me.button = button
        End Sub
    End Class

    Public Delegate Sub IToolbarEvents_ButtonClickEventHandler(ByVal sender As Object, ByVal e As IToolbarEvents_ButtonClickEvent)

    Public Class AxToolbar
        Inherits Panel
        Implements ISupportInitialize

        Public ReadOnly Buttons As New List(Of MSComctlLib.Button)
        Private ReadOnly mToolTip As New ToolTip
        Public Property OcxState As AxHost.State
        Public Event ButtonClick As IToolbarEvents_ButtonClickEventHandler

        ''' <summary>Adds a button at the right end of the bar.</summary>
        Public Function AddButton(ByVal key As String, ByVal caption As String, ByVal toolTipText As String) As MSComctlLib.Button
            Dim btn As New MSComctlLib.Button With {.Key = key}
            btn.ToolTip = mToolTip
            btn.Caption = caption
            btn.ToolTipText = toolTipText
            btn.Control.SetBounds(Buttons.Count * 48 + 2, 2, 46, 36)
            AddHandler btn.Control.Click, Sub() RaiseEvent ButtonClick(Me, New IToolbarEvents_ButtonClickEvent(btn))
            Buttons.Add(btn)
            Controls.Add(btn.Control)
            Return btn
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AxImageList
        Inherits Control
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State

        Public Sub New()
            Visible = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
