Imports System.Text
Imports Gecko

Public Class StdFunc

    Public Function IntVal(ByVal s As String) As Integer
        If s Is Nothing OrElse s = "" Then
            Return 0
        End If

        Dim isMinus As Boolean
        Dim length As Integer = s.Length
        Dim idx As Integer

        'Find start point.
        For idx = 0 To length - 1
            Select Case s.Chars(idx)
                Case " "c, ChrW(&H3000), ControlChars.Tab, ControlChars.Cr, ControlChars.Lf
                Case Else
                    Exit For
            End Select
        Next idx

        'Is number?
        If idx >= length Then
            Return 0
        End If

        'Is Positive or Negative
        Select Case s.Chars(idx)
            Case "-"c
                isMinus = True
                idx += 1
            Case "+"c
                idx += 1
            Case Else

        End Select

        'Changes the Integer if it can be found.
        Dim column As Integer
        Dim rv As Double = 0

        While idx < length
            Dim chCur As Char = s.Chars(idx)

            Select Case chCur
                Case " "c, ChrW(&H3000), ControlChars.Tab, ControlChars.Cr, ControlChars.Lf
                    idx += 1
                    Continue While
                Case "0"c
                    idx += 1
                    If column <> 0 Then
                        column += 1
                        rv = rv * 10 + Double.Parse(chCur.ToString())
                    End If
                Case "1"c To "9"c
                    idx += 1
                    column += 1
                    rv = rv * 10 + Double.Parse(chCur.ToString())
                Case Else
                    Exit While
            End Select
        End While

        If Double.IsInfinity(rv) Then
            Return 0
        End If

        Dim num As Integer

        If isMinus Then
            Try
                num = CInt(-rv)
            Catch ex As Exception
                num = 0
            End Try
        Else
            Try
                num = CInt(rv)
            Catch ex As Exception
                num = 0
            End Try
        End If

        Return num
    End Function

    Public Sub WaitMilliSec(ByVal num As Integer)

        If num > 60000 Then
            num = 60000
        End If

        Dim sw As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

        While True

            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)

            If sw.ElapsedMilliseconds > num Then
                Exit While
            End If

            If Std.e___StopFlag Then
                Exit While
            End If
        End While

        sw.Stop()
        sw.Reset()

    End Sub

    Public Sub WaitSec(ByVal num As Integer)

        WaitMilliSec(num * 1000)

    End Sub

    Private Function strToEncode(ByVal encode As String) As System.Text.Encoding

        encode = encode.ToLower().Trim().Replace("-", "").Replace("_", "")

        Select Case encode

            Case "utf8"
                Return System.Text.Encoding.UTF8

            Case "sjis", "shiftjis"
                Return System.Text.Encoding.GetEncoding("shift_jis")

            Case "iso2022jp", "jis"
                Return System.Text.Encoding.GetEncoding("iso-2022-jp")

            Case "eucjp", "euc"
                Return System.Text.Encoding.GetEncoding("euc-jp")

            Case Else
                Return System.Text.Encoding.UTF8

        End Select

    End Function

    Public Function FileWrite(ByVal filepath As String, ByVal str As String) As Boolean

        Try
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(filepath, False)
                sw.Write(str)
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function FileWrite(ByVal filepath As String, ByVal str As String, ByVal encode As String) As Boolean

        Try
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(filepath, False, strToEncode(encode))
                sw.Write(str)
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function FileWrite(ByVal filepath As String, ByVal str As String, ByVal encode As System.Text.Encoding) As Boolean

        Try
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(filepath, False, encode)
                sw.Write(str)
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function FileAppend(ByVal filepath As String, ByVal str As String) As Boolean

        Try
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(filepath, True)
                sw.Write(str)
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function FileAppend(ByVal filepath As String, ByVal str As String, ByVal encode As String) As Boolean

        Try
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(filepath, True, strToEncode(encode))
                sw.Write(str)
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function FileAppend(ByVal filepath As String, ByVal str As String, ByVal encode As System.Text.Encoding) As Boolean

        Try
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(filepath, True, encode)
                sw.Write(str)
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function FileRead(ByVal filepath As String) As String

        Try
            Return System.IO.File.ReadAllText(filepath)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function FileRead(ByVal filepath As String, ByVal encode As String) As String

        Try
            Return System.IO.File.ReadAllText(filepath, strToEncode(encode))
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function FileRead(ByVal filepath As String, ByVal encode As System.Text.Encoding) As String

        Try
            Return System.IO.File.ReadAllText(filepath, encode)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function FileReadLines(ByVal filepath As String) As String()

        Try
            Return System.IO.File.ReadAllLines(filepath)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function FileReadLines(ByVal filepath As String, ByVal encode As String) As String()

        Try
            Return System.IO.File.ReadAllLines(filepath, strToEncode(encode))
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function FileReadLines(ByVal filepath As String, ByVal encode As System.Text.Encoding) As String()

        Try
            Return System.IO.File.ReadAllLines(filepath, encode)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

End Class
