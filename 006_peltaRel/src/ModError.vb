''' <summary>
''' Maps VB error numbers to a number-and-description pair for display, covering the standard range
''' and this program's own codes 1000 to 1004 and 9999.
''' </summary>
Module ModError
    Public Const NO_ERROR As Integer = 0
    Private Const ERR_STD_001 As Integer = 1
    Private Const ERR_STD_999 As Integer = 999
    Public Const ERR_PARM_NOT_VALID As Integer = 1000
    Public Const ERR_LOAD_PARAM_STD As Integer = 1001
    Public Const ERR_LOAD_PARAM_ADV As Integer = 1002
    Public Const ERR_EXECUTE_QUERY_LIST As Integer = 1003
    Public Const ERR_TIPOLOGIA_LIST As Integer = 1004
    Public Const ERR_CUSTOM As Integer = 9999

    ''' <summary>
    ''' Result of GetErrorInformations; Number always equals the incoming error number.
    ''' </summary>
    Public Structure StrError
        Dim Description As String
        Dim Number As Integer
    End Structure

    ''' <summary>
    ''' Only the description varies: 0 gives an empty string, 1 to 999 and 9999 pass the error's own
    ''' text through, 1000 to 1004 get fixed Italian messages, and any other number, including 1005
    ''' to 9998 or negatives, gets a generic prefix followed by the original text.
    ''' </summary>
    Public Function GetErrorInformations(ByVal oError As ErrObject) As StrError
        Dim oStrError As StrError
        Dim iNumberError As Integer
        Dim sDescriptionError As String
        iNumberError = oError.Number
        Select Case oError.Number
            Case NO_ERROR
                sDescriptionError = ""
            Case ERR_STD_001 To ERR_STD_999
                sDescriptionError = oError.Description
            Case ERR_PARM_NOT_VALID
                sDescriptionError = "Parametri Lista non validi."
            Case ERR_LOAD_PARAM_STD
                sDescriptionError = "Attenzione si è verificato un errore nel caricamento dei parametri della lista Standard."
            Case ERR_LOAD_PARAM_ADV
                sDescriptionError = "Attenzione si è verificato un errore nel caricamento dei parametri della lista Advanced."
            Case ERR_EXECUTE_QUERY_LIST
                sDescriptionError = "Attenzione si è verificato un errore nell'esecuzione della query della lista."
            Case ERR_TIPOLOGIA_LIST
                sDescriptionError = "Tipologia lista non valida."
            Case ERR_CUSTOM
                sDescriptionError = oError.Description
            Case Else
                sDescriptionError = "Tipologia di errore non gestita" & vbCrLf & oError.Description
        End Select
        oStrError.Description = sDescriptionError
        oStrError.Number = iNumberError
        Return oStrError
    End Function
End Module
