' Scans a DataView row by row, in view order, and returns the position of the first row whose
' given column, read as text, starts with or equals the search string. Returns -1 when no row
' matches.
Imports System.Windows.Forms

Friend Module Extension_NLCodeBox

  <Runtime.CompilerServices.Extension>
  Public Function IndexOfStartsWithText(drv_p As DataView, memberIdx_p As Integer,
                                        text_p As String) As Integer
    For i = 0 To drv_p.Count - 1
      Dim ditem = drv_p(i)
      Dim item_text = ditem(memberIdx_p)
      ' A Nothing search text never matches. An empty search text matches the first row by prefix.
      If text_p IsNot Nothing AndAlso item_text.ToString.StartsWith(text_p) Then Return i
    Next
    Return -1
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IndexOfEqualText(drv_p As DataView, memberIdx_p As Integer,
                                   text_p As String) As Integer
    For i = 0 To drv_p.Count - 1
      Dim ditem = drv_p(i)
      Dim item_text = ditem(memberIdx_p)
      If text_p IsNot Nothing AndAlso item_text.ToString = text_p Then Return i
    Next
    Return -1
  End Function

End Module
