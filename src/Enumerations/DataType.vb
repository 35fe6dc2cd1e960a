' Names six data kinds; with no explicit values they are numbered 0 to 5 in the order declared.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Namespace Enumerations

    Public Enum DataType

#Region " Public Members "

        ''' <summary>
        ''' Ascii is 0, so an unassigned DataType variable holds Ascii.
        ''' </summary>
        Ascii
        Binary
        AsciiBinaryMix
        AsciiHighlyCompressible
        AsciiUltraCompressible
        AsciiFileCountBias

#End Region

    End Enum

End Namespace
