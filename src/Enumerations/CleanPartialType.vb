#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Namespace Enumerations

    ''' <summary>
    ''' Share of the volume fragmented when CleanType is PartialClean: a quarter, a third or a half.
    ''' </summary>
    Public Enum CleanPartialType

#Region " Public Members "

        ''' <summary>
        ''' Fragment quarter of the volume or disk
        ''' </summary>
        Quarter

        ''' <summary>
        ''' Fragment third of the volume or disk
        ''' </summary>
        Third

        ''' <summary>
        ''' Fragment half of the volume or disk
        ''' </summary>
        Half

#End Region

    End Enum

End Namespace
