' Stand-in for the Windows Common Controls ActiveX toolbar and image list (AxMSComctlLib.AxToolbar,
' AxMSComctlLib.AxImageList, MSComctlLib.Buttons/Button), which cannot be had here. A tool strip
' whose buttons, like the real toolbar's, are no child controls, with the members the program calls.
Imports System.ComponentModel

Namespace MSComctlLib
    Public Class Button
        Friend ReadOnly Item As New ToolStripButton With {.AutoSize = False, .Size = New Drawing.Size(46, 36)}

        Public Property Key As String

        Public Property Caption As String
            Get
                Return Item.Text
            End Get
            Set(ByVal value As String)
                Item.Text = value
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return Item.ToolTipText
            End Get
            Set(ByVal value As String)
                Item.ToolTipText = value
            End Set
        End Property
    End Class

    Public Class Buttons
        Implements IEnumerable

        Private ReadOnly mItems As ToolStripItemCollection

        Friend Sub New(ByVal items As ToolStripItemCollection)
            mItems = items
        End Sub

        ''' <summary>Adds a button at the right end of the bar.</summary>
        Public Function Add(Optional ByVal Index As Object = Nothing, Optional ByVal Key As Object = Nothing, Optional ByVal Caption As Object = Nothing) As Button
            ' Index is ignored, so the button always goes at the right end; Buttons.Add of the
            ' Common Controls toolbar inserts at that position. The key is not checked for being
            ' unique either, where the real collection refuses a duplicate key.
            Dim btn As New Button With {.Key = Key, .Caption = Caption}
            btn.Item.Tag = btn
            mItems.Add(btn.Item)
            Return btn
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            For Each item As ToolStripItem In mItems
                Yield item.Tag
            Next
        End Function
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
        Inherits ToolStrip
        Implements ISupportInitialize

        Public ReadOnly Property Buttons As New MSComctlLib.Buttons(Items)
        Public Property OcxState As AxHost.State
        Public Event ButtonClick As IToolbarEvents_ButtonClickEventHandler

        Public Sub New()
            MyBase.New()
            ' Sized by the form, as the real control; captions in the form's font.
            AutoSize = False
            GripStyle = ToolStripGripStyle.Hidden
            ResetFont()
        End Sub

        Protected Overrides Sub OnItemClicked(ByVal e As ToolStripItemClickedEventArgs)
            MyBase.OnItemClicked(e)
            RaiseEvent ButtonClick(Me, New IToolbarEvents_ButtonClickEvent(e.ClickedItem.Tag))
        End Sub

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
