#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Namespace Enumerations

    ''' <summary>
    ''' Chooses between fragmenting part of the volume and all of it.
    ''' </summary>
    Public Enum CleanType

#Region " Public Members "

        ''' <summary>
        ''' Fragment X amount of the volume or disk
        ''' </summary>
        PartialClean

        ''' <summary>
        ''' Fragment whole volume or disk
        ''' </summary>
        FullClean

#End Region

    End Enum

End Namespace
