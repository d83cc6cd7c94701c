' Lists the language files found in the program folder as radio buttons, lets the user pick one
' and saves the choice to the settings INI file. On load, the button array is rebuilt: each
' "language.*" file gets a button captioned with its Setup/Title entry and tagged with its full
' path, and the button matching the current language is checked. Checking a button makes only that
' one bold. OK writes the checked button's tag, and Cancel closes without saving. DefInstance
' creates the shared form on first use and again once it is disposed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmLanguage
    Inherits System.Windows.Forms.Form

    Dim IsInitializing As Boolean
    Private Shared m_vb6FormDefInstance As frmLanguage
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Highest index of the loaded buttons, so loops run from 0 to optCount inclusive.
    ''' </summary>
    Private optCount As Short

    Public Shared Property DefInstance() As frmLanguage
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmLanguage()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmLanguage)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim nI As Short
        Dim strValue As String

        ' The first checked button wins, and its tag holds the language file path.
        For nI = 0 To optCount

            If optLang.Item(nI).Checked = True Then
                strValue = optLang.Item(nI).Tag
                Exit For
            End If
        Next nI

        ' With no row chosen, the stored language is kept.
        If strValue = "" Then
            Me.Close()
            Exit Sub
        End If

        nI = WriteIni("Settings", "Language", strValue, IniFilename)

        ' With no language active yet, the new value is read back at once; otherwise it is only
        ' stored and the user is told it applies on the next start.
        If IniLanguage.LangINI = "" Then
            LangINI = getIni("Settings", "Language", "", IniFilename)
        Else
            MsgBox(GetMessage("The change of the language will be effective next time you start the program."), MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        End If

        Me.Close()

    End Sub

    Private Sub frmLanguage_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim Filename As String
        Dim nI As Short

        Call GetCaption(Me)

        ' Extra buttons from an earlier load are unloaded, and button 0 stays as the layout
        ' template.
        For nI = 1 To optLang.Count - 1
            optLang.Unload(nI)
        Next nI

        nI = 0
        optCount = 0

        Filename = Dir(Microsoft.VisualBasic.Compatibility.VB6.GetPath & "\language.*")
        Do While Filename <> ""
            ' Button 0 already exists, so only later files load a new button; for example, three
            ' files give indexes 0, 1 and 2, each stacked under the one before, with optCount
            ' ending at 2.
            If nI > optCount Then
                optLang.Load(nI)
                optLang(nI).Left = optLang(0).Left
                optLang(nI).Top = optLang(nI - 1).Top + optLang(nI - 1).Height
                optLang(nI).TabIndex = nI
                optLang(nI).Visible = True
                optCount = nI
                ' The frame grows to end 10 units below the last button.
                frmLang.Height = optLang(nI).Top + optLang(nI).Height + (10)
            End If
            optLang.Item(nI).Text = GENERAL.getIni("Setup", "Title", "Unknown", Microsoft.VisualBasic.Compatibility.VB6.GetPath & "\" & Filename)
            optLang.Item(nI).Tag = Microsoft.VisualBasic.Compatibility.VB6.GetPath & "\" & Filename
            nI = nI + 1
            Filename = Dir()
        Loop

        For nI = 0 To optCount
            ' Matches on the full path stored in the tag.
            If optLang.Item(nI).Tag = IniLanguage.LangINI Then
                optLang.Item(nI).Checked = 1
                Exit For
            End If
        Next nI

        ' The form height follows the frame's new height.
        Me.Height = frmLang.Top + frmLang.Height + (40)
        Call CenterForm(Me)

    End Sub

    Private Sub optLang_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLang.CheckedChanged

        If IsInitializing Then Exit Sub

        If eventSender.Checked Then
            Dim Index As Short = optLang.GetIndex(eventSender)
            Dim nI As Short

            For nI = 0 To optCount
                ' Passing nI = Index makes the checked button bold and every other button regular.
                optLang(nI).Font = Microsoft.VisualBasic.Compatibility.VB6.FontChangeBold(optLang(nI).Font, nI = Index)
            Next nI
        End If

    End Sub
End Class
