''' <summary>
''' The button style that ButPropertyClass reports. Bitmap buttons share the value of ButBitmap;
''' bitmap buttons designed by the wizard are reported as ButtonStyleForWeb.
''' </summary>
Public Enum ButtonStyle
    ButtonStyleFromBitmap = OBJBut.ButBitmap
    ButtonStyleForWeb = 4
End Enum
