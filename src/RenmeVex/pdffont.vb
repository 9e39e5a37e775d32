' Lists the font choices used by the settings fields; Courier comes first, so it is zero and the
' default.
Namespace RenmeVex
Public Enum pdfFont
    Courier
    Courier_Bold
    Courier_BoldOblique
    Courier_Oblique
    Helvetica
    Helvetica_Bold
    Helvetica_BoldOblique
    Helvetica_Oblique
    Symbol
    Times_Roman
    Times_Bold
    Times_BoldItalic
    Times_Italic
    ZapfDingbats
    Empty
End Enum
End Namespace
