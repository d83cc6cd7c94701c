' Stand-in for the control arrays of Microsoft.VisualBasic.Compatibility.VB6, which is not
' available on this machine or from a package registry. Only the members that the program calls.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>A set of controls of one type addressed by a Short index, as a VB6 control array.</summary>
    Public MustInherit Class BaseControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly mItems As New SortedDictionary(Of Short, T)

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Short) As T
            Get
                Return mItems(index)
            End Get
        End Property

        Public Function Count() As Short
            Return CShort(mItems.Count)
        End Function

        Public Sub SetIndex(ByVal ctl As T, ByVal index As Short)
            mItems(index) = ctl
            HookUp(ctl)
        End Sub

        Public Function GetIndex(ByVal ctl As Object) As Short
            For Each pair As KeyValuePair(Of Short, T) In mItems
                If pair.Value Is ctl Then Return pair.Key
            Next
            Return -1
        End Function

        ''' <summary>Creates member index as a hidden copy of the lowest member, on the same parent.</summary>
        Public Sub Load(ByVal index As Short)
            ' In this stub the new member copies only Bounds, Font and Text from the
            ' lowest-indexed member, while the library's Load copies that member's other
            ' properties as well.
            Dim template As T = mItems.Values.First()
            Dim ctl As T = DirectCast(Activator.CreateInstance(GetType(T)), T)
            ctl.Bounds = template.Bounds
            ctl.Font = template.Font
            ctl.Text = template.Text
            ctl.Visible = False
            If template.Parent IsNot Nothing Then template.Parent.Controls.Add(ctl)
            SetIndex(ctl, index)
        End Sub

        Public Sub Unload(ByVal index As Short)
            Dim ctl As T = mItems(index)
            mItems.Remove(index)
            If ctl.Parent IsNot Nothing Then ctl.Parent.Controls.Remove(ctl)
            ctl.Dispose()
        End Sub

        Protected Overridable Sub HookUp(ByVal ctl As T)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray(Of Label)

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits BaseControlArray(Of RadioButton)

        Public Event CheckedChanged As EventHandler

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Protected Overrides Sub HookUp(ByVal ctl As RadioButton)
            AddHandler ctl.CheckedChanged, Sub(sender, e) RaiseEvent CheckedChanged(sender, e)
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits BaseControlArray(Of PictureBox)

        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Protected Overrides Sub HookUp(ByVal ctl As PictureBox)
            AddHandler ctl.MouseDown, Sub(sender, e) RaiseEvent MouseDown(sender, e)
            AddHandler ctl.MouseUp, Sub(sender, e) RaiseEvent MouseUp(sender, e)
        End Sub
    End Class

End Namespace
