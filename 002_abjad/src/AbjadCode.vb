''' <summary>
''' The three ways of counting a text's abjad value: kabir adds each letter's value, saghir each
''' value less its nines and vasit each value less its twelves.
''' </summary>
Public Enum abjadType
    saghir
    vasit
    kabir
End Enum

Public Module AbjadCode
    ' The letters in abjad order, worth 1 to 9, 10 to 90, 100 to 900 and 1000.
    Private Const Letters As String = "ابجدهوزحطیکلمنسعفصقرشتثخذضظغ"
    ' Persian letters and other written forms take the value of the base letter below them.
    Private Const Forms As String = "پچژگآأإيىئكةؤ"
    Private Const BaseLetters As String = "بجزکااایییکهو"

    Public Function getAbjadCode(ByVal text As String, ByVal type As abjadType) As Integer
        Dim total As Integer = 0
        For Each letter As Char In text
            Dim value As Integer = kabirValue(letter)
            If type = abjadType.saghir Then value = value Mod 9
            If type = abjadType.vasit Then value = value Mod 12
            total += value
        Next
        Return total
    End Function

    ''' <summary>A letter's kabir value; any other character is worth 0.</summary>
    Private Function kabirValue(ByVal letter As Char) As Integer
        If Forms.IndexOf(letter) >= 0 Then letter = BaseLetters(Forms.IndexOf(letter))
        Dim position As Integer = Letters.IndexOf(letter)
        If position < 0 Then Return 0
        Return CInt(10 ^ (position \ 9)) * (position Mod 9 + 1)
    End Function
End Module
