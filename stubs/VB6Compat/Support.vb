' Stand-in for the module members of Microsoft.VisualBasic.Compatibility.VB6 (not available on this
' machine or from a package registry). Only the members that the program calls.
Imports System.Drawing

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        Private Const TwipsPerPixel As Single = 15

        ''' <summary>VB6 Format: handed on to Strings.Format.</summary>
        Public Function Format(ByVal expression As Object, Optional ByVal style As String = "") As String
            Return Strings.Format(expression, style)
        End Function

        ''' <summary>The folder of the running program, without a trailing separator (App.Path).</summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Function GetPath() As String
            Return System.IO.Path.GetDirectoryName(ProgramAssembly(System.Reflection.Assembly.GetCallingAssembly()).Location)
        End Function

        ''' <summary>The running program's file name without extension (App.EXEName).</summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Function GetEXEName() As String
            Return System.IO.Path.GetFileNameWithoutExtension(ProgramAssembly(System.Reflection.Assembly.GetCallingAssembly()).Location)
        End Function

        ''' <summary>The program's assembly; in a host without one (a test runner) the caller's.</summary>
        Private Function ProgramAssembly(ByVal caller As System.Reflection.Assembly) As System.Reflection.Assembly
            Dim entry As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
            If entry Is Nothing Then Return caller
            Return entry
        End Function

        Public Function GetItemData(ByVal list As Object, ByVal index As Integer) As Integer
            Dim item As Object = list.Items(index)
            If TypeOf item Is ListBoxItem Then Return DirectCast(item, ListBoxItem).ItemData
            Return 0
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixel
        End Function

        Public Function PixelsToTwipsY(ByVal y As Double) As Double
            Return y * TwipsPerPixel
        End Function

        Public Function TwipsToPixelsX(ByVal x As Double) As Double
            Return x / TwipsPerPixel
        End Function

        Public Function TwipsToPixelsY(ByVal y As Double) As Double
            Return y / TwipsPerPixel
        End Function

        Public Function FontChangeBold(ByVal currentFont As Font, ByVal bold As Boolean) As Font
            Dim style As FontStyle = If(bold, currentFont.Style Or FontStyle.Bold, currentFont.Style And Not FontStyle.Bold)
            Return New Font(currentFont, style)
        End Function
    End Module

    ''' <summary>A list entry with the VB6 ItemData number beside its text.</summary>
    Public Class ListBoxItem
        Public ItemString As String
        Public ItemData As Integer

        Public Sub New(ByVal itemString As String, ByVal itemData As Integer)
            Me.ItemString = itemString
            Me.ItemData = itemData
        End Sub

        Public Overrides Function ToString() As String
            Return ItemString
        End Function
    End Class

End Namespace
