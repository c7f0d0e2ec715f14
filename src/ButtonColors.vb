''' <summary>
''' Groups two border colors and four fill colors into one value.
''' </summary>
Public Structure ButtonColors

    Public BorderColor1, BorderColor2 As Color
    Public FillColor1, FillColor2, FillColor3, FillColor4 As Color

End Structure
