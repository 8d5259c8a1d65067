''' <summary>
''' Checks a CPF or a CNPJ by its check digits. The text may carry the mask (dots or commas,
''' dash, slash, spaces); anything that is not 11 (CPF) or 14 (CNPJ) digits is simply invalid.
''' </summary>
Public Class valida_CNPJ_CPF

    Private _cpf As String
    Private _cnpj As String

    Public Property cpf() As String
        Get
            Return _cpf
        End Get
        Set(ByVal value As String)
            _cpf = value
        End Set
    End Property

    Public Property cnpj() As String
        Get
            Return _cnpj
        End Get
        Set(ByVal value As String)
            _cnpj = value
        End Set
    End Property

    ''' <summary>
    ''' 11 digits, not all the same, both check digits right (weights 10..2 and 11..2).
    ''' </summary>
    Public ReadOnly Property isCpfValido() As Boolean
        Get
            Dim d As String = Digitos(_cpf)
            If d.Length <> 11 Then Return False
            If d = New String(d(0), 11) Then Return False
            Return DigitoModulo11(d.Substring(0, 9), New Integer() {10, 9, 8, 7, 6, 5, 4, 3, 2}) = Val(d(9)) _
               And DigitoModulo11(d.Substring(0, 10), New Integer() {11, 10, 9, 8, 7, 6, 5, 4, 3, 2}) = Val(d(10))
        End Get
    End Property

    ''' <summary>
    ''' 14 digits, not all the same, both check digits right (weights 5..2,9..2 and 6..2,9..2).
    ''' </summary>
    Public ReadOnly Property isCnpjValido() As Boolean
        Get
            Dim d As String = Digitos(_cnpj)
            If d.Length <> 14 Then Return False
            If d = New String(d(0), 14) Then Return False
            Return DigitoModulo11(d.Substring(0, 12), New Integer() {5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}) = Val(d(12)) _
               And DigitoModulo11(d.Substring(0, 13), New Integer() {6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}) = Val(d(13))
        End Get
    End Property

    ''' <summary>
    ''' Drops the mask characters. Returns "" when anything else than digits is left, so such
    ''' text fails the length tests.
    ''' </summary>
    Private Shared Function Digitos(ByVal texto As String) As String
        If texto Is Nothing Then Return ""
        Dim s As New System.Text.StringBuilder
        For Each c As Char In texto
            If c >= "0"c And c <= "9"c Then
                s.Append(c)
            ElseIf c <> "."c And c <> ","c And c <> "-"c And c <> "/"c And c <> " "c Then
                Return ""
            End If
        Next
        Return s.ToString
    End Function

    ''' <summary>
    ''' Sum of digit times weight; remainder by 11 below 2 gives 0, else 11 minus the remainder.
    ''' </summary>
    Private Shared Function DigitoModulo11(ByVal numero As String, ByVal pesos() As Integer) As Integer
        Dim soma As Integer = 0
        For i As Integer = 0 To pesos.Length - 1
            soma += (AscW(numero(i)) - AscW("0"c)) * pesos(i)
        Next
        Dim resto As Integer = soma Mod 11
        If resto < 2 Then Return 0
        Return 11 - resto
    End Function

End Class
