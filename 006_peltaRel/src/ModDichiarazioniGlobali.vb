' Declares a shared ListCall value that any code in the program can set and read.
Option Explicit On
Imports System.Windows.Forms
Imports System

Module ModDichiarazioniGlobali

    Public Enum ListCall
        NONEClass
        COMClass
        NETClass
    End Enum
    ''' <summary>
    ''' Starts as NONEClass, the enum's zero member, until code assigns it.
    ''' </summary>
    Public oListCallFrom As ListCall

End Module
