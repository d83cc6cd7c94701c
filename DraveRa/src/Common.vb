''' <summary>
''' Tracks the free index ranges of a parameter area and formats them for display, and also reads
''' one character of a bit string. UpdateFreeParamArea removes a compensation range from a
''' SortedList of FreeParameterArea entries. Each entry is keyed by its start index as five-digit
''' text, which keeps the list in numeric order. GenFreeAreaString then renders the remaining ranges
''' and marks which of them can hold a full table.
''' </summary>
Module Common
    ''' <summary>
    ''' An inclusive index range; its size is IndexEnd - IndexStart + 1.
    ''' </summary>
    Class FreeParameterArea
        Dim mshtIndexStart As Short
        Dim mshtIndexEnd As Short
        Sub New(ByVal shtStart As Short, ByVal shtEnd As Short)
            mshtIndexStart = shtStart
            mshtIndexEnd = shtEnd
        End Sub
        Property IndexStart() As Short
            Get
                Return mshtIndexStart
            End Get
            Set(ByVal Value As Short)
                mshtIndexStart = Value
            End Set
        End Property
        Property IndexEnd() As Short
            Get
                Return mshtIndexEnd
            End Get
            Set(ByVal Value As Short)
                mshtIndexEnd = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Ranges smaller than shtMaxPointCount are shown in round brackets and the rest in square
    ''' brackets, e.g. 10~19 with a maximum of 20 gives " (10~19)". With an empty list the result is
    ''' Nothing.
    ''' </summary>
    Public Function GenFreeAreaString(ByRef slFreeParamArea As SortedList, ByVal shtMaxPointCount As Short) As String
        Dim intCounter As Integer
        Dim FP As FreeParameterArea
        Dim strResult As String

        For intCounter = 0 To slFreeParamArea.Count - 1
            FP = CType(slFreeParamArea.GetByIndex(intCounter), FreeParameterArea)
            If FP.IndexEnd - FP.IndexStart + 1 < shtMaxPointCount Then
                strResult = strResult & " (" & FP.IndexStart & "~" & FP.IndexEnd & ")"
            Else
                strResult = strResult & " [" & FP.IndexStart & "~" & FP.IndexEnd & "]"
            End If
        Next intCounter
        Return strResult
    End Function
    ''' <summary>
    ''' Removes shtCompStart..shtCompEnd from the free ranges: fully covered ranges are dropped,
    ''' partly covered ones are trimmed, and a range containing it is split, e.g. free 0~99 minus
    ''' 10~19 leaves 0~9 and 20~99. A range of 0 to 0 changes nothing.
    ''' </summary>
    Public Sub UpdateFreeParamArea(ByRef slFreeParamArea As SortedList, ByVal shtCompStart As Short, ByVal shtCompEnd As Short)
        'I think this function may cause some mistakes, it does not give the right display
        'of the free memory space, but it used to work correctly
        Dim intCounter As Integer
        Dim FreeParamArea As FreeParameterArea
        Dim FP As FreeParameterArea
        Dim FPNew As FreeParameterArea
        Dim slTempAdd As SortedList
        slTempAdd = New SortedList
        If shtCompStart > shtCompEnd Then
            MsgBox(IniLanguage.GetMessage("The compensation start index should be smaller than the compensation end index"), MsgBoxStyle.Critical, "DraveRa Error")
            Exit Sub
        ElseIf shtCompStart = 0 And shtCompEnd = 0 Then
            Exit Sub
        Else
            ' Walks backwards so Remove cannot shift entries not yet visited; new ranges wait in
            ' slTempAdd so the walk's indices stay fixed.
            For intCounter = slFreeParamArea.Count - 1 To 0 Step -1
                FP = CType(slFreeParamArea.GetByIndex(intCounter), FreeParameterArea)
                If FP.IndexStart >= shtCompStart And FP.IndexEnd <= shtCompEnd Then
                    'totally covered
                    slFreeParamArea.Remove(FP.IndexStart.ToString("00000"))
                ElseIf FP.IndexStart >= shtCompStart And FP.IndexEnd > shtCompEnd And FP.IndexStart <= shtCompEnd Then
                    'Right side covered.
                    slTempAdd.Add((shtCompEnd + 1).ToString("00000"), New FreeParameterArea(shtCompEnd + 1, FP.IndexEnd))
                    slFreeParamArea.Remove(FP.IndexStart.ToString("00000"))

                ElseIf FP.IndexStart < shtCompStart And FP.IndexEnd <= shtCompEnd And FP.IndexEnd >= shtCompStart Then
                    'Left side covered
                    FP.IndexEnd = shtCompStart - 1
                ElseIf FP.IndexStart < shtCompStart And FP.IndexEnd > shtCompEnd Then
                    'In the middle
                    FPNew = New FreeParameterArea(shtCompEnd + 1, FP.IndexEnd)
                    ' Only IndexEnd changes on the existing entry, so its start-index key stays
                    ' correct.
                    FP.IndexEnd = shtCompStart - 1
                    slTempAdd.Add(FPNew.IndexStart.ToString("00000"), FPNew)
                End If
            Next intCounter
            For intCounter = 0 To slTempAdd.Count - 1
                FP = CType(slTempAdd.GetByIndex(intCounter), FreeParameterArea)
                ' SortedList.Add throws if a range with the same start key is already present.
                slFreeParamArea.Add(FP.IndexStart.ToString("00000"), FP)
            Next
            For intCounter = 0 To slFreeParamArea.Count - 1
                FreeParamArea = CType(slFreeParamArea.GetByIndex(intCounter), FreeParameterArea)
            Next intCounter
        End If
    End Sub
    ''' <summary>
    ''' Counts bits from the right end of an 8-character string, e.g. "00100000" with iBit 5 reads
    ''' position 2 and returns "1". For iBit above 7, or a string too short for the position, the
    ''' function returns Nothing.
    ''' </summary>
    Public Function GetBit(ByRef sParameter As String, ByVal iBit As Integer) As String
        '-----------------------------------------------------------------------------------------------
        'Goal: Get a special bit value from a BYTE
        'Reserved variables or RAM: None
        'Input:
        '   sParameter      -- a special parameter
        '   iBit            -- the bit to get
        'Output:
        '   value of the bit
        'Remark: None
        '******************************************************************************************************
        If iBit <= 7 Then
            ' 5 - 1 = 4	7 - 1 = 6 --> Get the second bit from left
            If (7 - iBit) < sParameter.Length Then
                Return sParameter.Substring(7 - iBit, 1)
            End If
        End If
    End Function
End Module
