' Converts between six-digit hex color strings and Color values. RGBToColor checks the text with
' IsRGB before parsing it, and returns Nothing (an empty Color) when the text is invalid or
' parsing fails. ColorToRGB formats only the red, green and blue channels, so alpha is lost on a
' round trip.
Imports System.Text.RegularExpressions

Namespace Common
    Public Class Colors
        Public Shared Function RGBToColor(ByVal rrggbb As String) As Color
            If IsRGB(rrggbb) = False Then
                Return Nothing
            End If

            Dim rgb As Color = Nothing
            Try
                Dim b As Integer
                Dim g As Integer
                ' Each two-character pair is parsed as hex; for example "FF8000" gives 255, 128
                ' and 0.
                Dim r As Integer = Integer.Parse(rrggbb.Substring(0, 2), System.Globalization.NumberStyles.HexNumber)
                g = Integer.Parse(rrggbb.Substring(2, 2), System.Globalization.NumberStyles.HexNumber)
                b = Integer.Parse(rrggbb.Substring(4, 2), System.Globalization.NumberStyles.HexNumber)
                rgb = Color.FromArgb(r, g, b)
            Catch ex As Exception
                rgb = Nothing
            End Try

            Return rgb
        End Function

        Public Shared Function ColorToRGB(ByVal c As Color) As String
            ' X2 gives uppercase hex digits. Callers that compare against LogInfo.RGB lowercase
            ' the result.
            Dim rgb As String = String.Format("{0:X2}{1:X2}{2:X2}", c.R, c.G, c.B)
            Return rgb
        End Function

        Public Shared Function IsRGB(ByVal expression As String) As Boolean
            If expression.Length <> 6 Then
                Return False
            End If

            ' Together with the length check, this accepts only strings of exactly six hex digits
            ' in either case.
            If Regex.IsMatch(expression, "^[0-9a-fA-F]+$") = True Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class
End Namespace
