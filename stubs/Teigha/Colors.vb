' Stand-in for the Teigha (ODA .NET) library, namespace Teigha.Colors — not the real library.
Namespace Teigha.Colors

    ''' <summary>
    ''' This stub lists five methods, unlike Teigha, whose enum also has ByPen, Foreground, LayerOff
    ''' and LayerFrozen (196 to 199) between ByAci and None.
    ''' </summary>
    Public Enum ColorMethod
        ByLayer = 192
        ByBlock = 193
        ByColor = 194
        ByAci = 195
        None = 200
    End Enum

    Public Class Color
        Public ReadOnly Property ColorMethod As ColorMethod
        Public ReadOnly Property ColorIndex As Short
        Public ReadOnly Property ColorValue As System.Drawing.Color

        Friend Sub New(m As ColorMethod, i As Short, c As System.Drawing.Color)
            ColorMethod = m : ColorIndex = i : ColorValue = c
        End Sub

        Public Shared Function FromColorIndex(colorMethod As ColorMethod, colorIndex As Short) As Color
            Return New Color(colorMethod, colorIndex, System.Drawing.Color.Empty)
        End Function

        Public Shared Function FromColor(value As System.Drawing.Color) As Color
            Return New Color(ColorMethod.ByColor, 256, value)
        End Function

        ' File text: method,index,argb
        Public Overrides Function ToString() As String
            Return CInt(ColorMethod) & "," & ColorIndex & "," & ColorValue.ToArgb()
        End Function

        Friend Shared Function Parse(s As String) As Color
            Dim p = s.Split(","c)
            Return New Color(CType(CInt(p(0)), ColorMethod), CShort(p(1)), System.Drawing.Color.FromArgb(CInt(p(2))))
        End Function
    End Class

End Namespace
