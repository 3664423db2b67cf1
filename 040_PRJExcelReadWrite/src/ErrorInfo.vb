' Holds one validation error's sheet number, subject code, row, column and message, each
' defaulting to zero or empty.
Option Strict On
Option Explicit On

Public Class ErrorInfo

    ''' <summary>シートNo</summary>
    Public Property SheetNo As Integer = 0

    ''' <summary>教科CD</summary>
    Public Property SubjectCd As Integer = 0

    ''' <summary>行</summary>
    Public Property Row As Integer = 0
    ''' <summary>列</summary>
    Public Property Col As Integer = 0

    ''' <summary>エラーメッセージ</summary>
    Public Property ErrorMessage As String = String.Empty
End Class
