''' <summary>
''' Holds a SQL select list and, for each entry, its zero-based position in that list, so a row read
''' with this list can be indexed by name instead of by a bare number. The list and the constants
''' agree only while every entry keeps its place: inserting, removing or reordering an entry in
''' TC_TD_LISTACAMPI shifts every later position, and each affected constant must be renumbered to
''' match. The constants are grouped by meaning, not by position, so the numbers below jump back and
''' forth.
''' </summary>
Module ModTableTurboDoc
    ''' <summary>
    ''' Entries are comma-separated with no spaces, and id counts as 0; for example, FlagDupKey is
    ''' the twelfth entry, so its position is 11. Three entries are the literal 0 aliased as
    ''' SaveFormatColor, SaveFormatBN and IdFincatura, so positions 19, 20 and 55 always read zero
    ''' rather than a stored value.
    ''' </summary>
    Public Const TC_TD_LISTACAMPI As String = "id,TipoDoc,NumProt,DataProt,Numdoc,DataDoc,campokey1,campokey2,campokey3,campokey4,CampoKey5,FlagDupKey,dato1,dato2,dato3,dato4,tabd0,tabd1,tabd2,0 AS SaveFormatColor,0 AS SaveFormatBN,Partenza,Obbligatori,Storico,Lista1,Lista2,Lista3,Lista4,Lista5,Lista6,Lista7,Obb1,Obb2,Obb3,Obb4,Obb5,Obb6,Obb7,Obb8,Obb9,Obb10,Obb11,Obb12,Obb13,Obb14,Stp1,Stp2,Stp3,Stp4,Stp5,Stp6,Stp7,Stp8,Stp9,Riservato,0 AS IdFincatura,UffDef,Zoom,campokey6,campokey7,campokey8,campokey9,CampoKey10,Lista8,Lista9,Lista10,Lista11,Lista12,Obb15,Obb16,Obb17,Obb18,Obb19,Stp10,Stp11,Stp12,Stp13,Stp14,PthImg,TCAMPO_1,TCAMPO_2,TCAMPO_3,TCAMPO_4,TCAMPO_5,TCAMPO_6,TCAMPO_7,TCAMPO_8,TCAMPO_9,TCAMPO_10,TCAMPO_11,TCAMPO_12,TCAMPO_13,TCAMPO_14,TCAMPO_15,TCAMPO_16,TCAMPO_17,TCAMPO_18,TCAMPO_19,TCAMPO_20,TCAMPO_21,COMBO_1,COMBO_2,COMBO_3,COMBO_4,COMBO_5,COMBO_6,COMBO_7,COMBO_8,COMBO_9,COMBO_10,StatoTDoc,ParentFld_1,ParentFld_2,ParentFld_3,ParentFld_4,ParentFld_5,ParentFld_6,ParentFld_7,ParentFld_8,ParentFld_9,ParentFld_10,ParentFld_11,ParentFld_12,ParentFld_13,ParentFld_14,ParentFld_15,ParentFld_16,ParentFld_17,ParentFld_18,ParentFld_19,ParentFld_20,ParentFld_21,WebAttivo,StoricoAttributi,StoricoImmagini,StoricoAllegati,FlgGestNoteDoc"
    ''' <summary>
    ''' Positions 0 to 5 are the first six entries, from id to DataDoc, in list order.
    ''' </summary>
    Public Const TC_TD_FLD_ID As Integer = 0
    Public Const TC_TD_TIPODOC As Integer = 1
    Public Const TC_TD_NUMPROT As Integer = 2
    Public Const TC_TD_DATAPROT As Integer = 3
    Public Const TC_TD_NUMDOC As Integer = 4
    Public Const TC_TD_DATADOC As Integer = 5
    ''' <summary>
    ''' Key columns form two separate runs: campokey1 to CampoKey5 sit at 6 to 10, and campokey6 to
    ''' CampoKey10 come after Zoom at 58 to 62, so KEY5 and KEY6 are not adjacent.
    ''' </summary>
    Public Const TC_TD_KEY1 As Integer = 6
    Public Const TC_TD_KEY2 As Integer = 7
    Public Const TC_TD_KEY3 As Integer = 8
    Public Const TC_TD_KEY4 As Integer = 9
    Public Const TC_TD_KEY5 As Integer = 10
    Public Const TC_TD_KEY6 As Integer = 58
    Public Const TC_TD_KEY7 As Integer = 59
    Public Const TC_TD_KEY8 As Integer = 60
    Public Const TC_TD_KEY9 As Integer = 61
    Public Const TC_TD_KEY10 As Integer = 62
    ''' <summary>
    ''' dato1 to dato4 follow FlagDupKey at 12 to 15, then tabd0 to tabd2 follow at 16 to 18.
    ''' </summary>
    Public Const TC_TD_DATO1 As Integer = 12
    Public Const TC_TD_DATO2 As Integer = 13
    Public Const TC_TD_DATO3 As Integer = 14
    Public Const TC_TD_DATO4 As Integer = 15
    Public Const TC_TD_TAB0 As Integer = 16
    Public Const TC_TD_TAB1 As Integer = 17
    Public Const TC_TD_TAB2 As Integer = 18
    ''' <summary>
    ''' Lista1 to Lista7 occupy 24 to 30, right after Storico; Lista8 to Lista12 continue at 63 to
    ''' 67, right after CampoKey10.
    ''' </summary>
    Public Const TC_TD_LISTA1 As Integer = 24
    Public Const TC_TD_LISTA2 As Integer = 25
    Public Const TC_TD_LISTA3 As Integer = 26
    Public Const TC_TD_LISTA4 As Integer = 27
    Public Const TC_TD_LISTA5 As Integer = 28
    Public Const TC_TD_LISTA6 As Integer = 29
    Public Const TC_TD_LISTA7 As Integer = 30
    Public Const TC_TD_LISTA8 As Integer = 63
    Public Const TC_TD_LISTA9 As Integer = 64
    Public Const TC_TD_LISTA10 As Integer = 65
    Public Const TC_TD_LISTA11 As Integer = 66
    Public Const TC_TD_LISTA12 As Integer = 67
    ''' <summary>
    ''' The number in each OBB constant name is two higher than the Obb column it addresses: 31 is
    ''' Obb1 and 44 is Obb14, while 68 is Obb15 and 72 is Obb19.
    ''' </summary>
    Public Const TC_TD_OBB3 As Integer = 31
    Public Const TC_TD_OBB4 As Integer = 32
    Public Const TC_TD_OBB5 As Integer = 33
    Public Const TC_TD_OBB6 As Integer = 34
    Public Const TC_TD_OBB7 As Integer = 35
    Public Const TC_TD_OBB8 As Integer = 36
    Public Const TC_TD_OBB9 As Integer = 37
    Public Const TC_TD_OBB10 As Integer = 38
    Public Const TC_TD_OBB11 As Integer = 39
    Public Const TC_TD_OBB12 As Integer = 40
    Public Const TC_TD_OBB13 As Integer = 41
    Public Const TC_TD_OBB14 As Integer = 42
    Public Const TC_TD_OBB15 As Integer = 43
    Public Const TC_TD_OBB16 As Integer = 44
    Public Const TC_TD_OBB17 As Integer = 68
    Public Const TC_TD_OBB18 As Integer = 69
    Public Const TC_TD_OBB19 As Integer = 70
    Public Const TC_TD_OBB20 As Integer = 71
    Public Const TC_TD_OBB21 As Integer = 72
    ''' <summary>
    ''' Stp1 to Stp9 run from 45 to 53, ending just before Riservato, and Stp10 to Stp14 run from 73
    ''' to 77, ending just before PthImg.
    ''' </summary>
    Public Const TC_TD_STP1 As Integer = 45
    Public Const TC_TD_STP2 As Integer = 46
    Public Const TC_TD_STP3 As Integer = 47
    Public Const TC_TD_STP4 As Integer = 48
    Public Const TC_TD_STP5 As Integer = 49
    Public Const TC_TD_STP6 As Integer = 50
    Public Const TC_TD_STP7 As Integer = 51
    Public Const TC_TD_STP8 As Integer = 52
    Public Const TC_TD_STP9 As Integer = 53
    Public Const TC_TD_STP10 As Integer = 73
    Public Const TC_TD_STP11 As Integer = 74
    Public Const TC_TD_STP12 As Integer = 75
    Public Const TC_TD_STP13 As Integer = 76
    Public Const TC_TD_STP14 As Integer = 77
    ''' <summary>
    ''' TCAMPO_1 to TCAMPO_21 fill 79 to 99 and COMBO_1 to COMBO_10 fill 100 to 109 with no gaps, so
    ''' each constant is 78 plus its TCAMPO number or 99 plus its COMBO number.
    ''' </summary>
    Public Const TC_TD_TCAMPO_1 As Integer = 79
    Public Const TC_TD_TCAMPO_2 As Integer = 80
    Public Const TC_TD_TCAMPO_3 As Integer = 81
    Public Const TC_TD_TCAMPO_4 As Integer = 82
    Public Const TC_TD_TCAMPO_5 As Integer = 83
    Public Const TC_TD_TCAMPO_6 As Integer = 84
    Public Const TC_TD_TCAMPO_7 As Integer = 85
    Public Const TC_TD_TCAMPO_8 As Integer = 86
    Public Const TC_TD_TCAMPO_9 As Integer = 87
    Public Const TC_TD_TCAMPO_10 As Integer = 88
    Public Const TC_TD_TCAMPO_11 As Integer = 89
    Public Const TC_TD_TCAMPO_12 As Integer = 90
    Public Const TC_TD_TCAMPO_13 As Integer = 91
    Public Const TC_TD_TCAMPO_14 As Integer = 92
    Public Const TC_TD_TCAMPO_15 As Integer = 93
    Public Const TC_TD_TCAMPO_16 As Integer = 94
    Public Const TC_TD_TCAMPO_17 As Integer = 95
    Public Const TC_TD_TCAMPO_18 As Integer = 96
    Public Const TC_TD_TCAMPO_19 As Integer = 97
    Public Const TC_TD_TCAMPO_20 As Integer = 98
    Public Const TC_TD_TCAMPO_21 As Integer = 99
    Public Const TC_TD_COMBO_1 As Integer = 100
    Public Const TC_TD_COMBO_2 As Integer = 101
    Public Const TC_TD_COMBO_3 As Integer = 102
    Public Const TC_TD_COMBO_4 As Integer = 103
    Public Const TC_TD_COMBO_5 As Integer = 104
    Public Const TC_TD_COMBO_6 As Integer = 105
    Public Const TC_TD_COMBO_7 As Integer = 106
    Public Const TC_TD_COMBO_8 As Integer = 107
    Public Const TC_TD_COMBO_9 As Integer = 108
    Public Const TC_TD_COMBO_10 As Integer = 109
    ''' <summary>
    ''' StatoTDoc is entry 110, between COMBO_10 and ParentFld_1.
    ''' </summary>
    Public Const TC_TD_STATODOC As Integer = 110
    ''' <summary>
    ''' Storico sits early at 23, while StoricoAttributi, StoricoImmagini and StoricoAllegati sit
    ''' near the end at 133 to 135.
    ''' </summary>
    Public Const TC_TD_STORICO As Integer = 23
    Public Const TC_TD_STORICOATTRIBUTI As Integer = 133
    Public Const TC_TD_STORICOIMMAGINI As Integer = 134
    Public Const TC_TD_STORICOALLEGATI As Integer = 135
    Public Const TC_TD_FLAGDUPKEY As Integer = 11
    Public Const TC_TD_PARTENZA As Integer = 21
    Public Const TC_TD_OBBLIGATORI As Integer = 22
    Public Const TC_TD_RISERVATO As Integer = 54
    Public Const TC_TD_UFFDEF As Integer = 56
    Public Const TC_TD_ZOOM As Integer = 57
    Public Const TC_TD_PTHIMG As Integer = 78
    Public Const TC_TD_WEBATTIVO As Integer = 132
    ''' <summary>
    ''' IdFincatura, SaveFormatColor and SaveFormatBN index the constant-zero entries of the list.
    ''' </summary>
    Public Const TC_TD_IDFINCATURA As Integer = 55
    Public Const TC_TD_SAVEFORMATCOLOR As Integer = 19
    Public Const TC_TD_SAVEFORMABN As Integer = 20
    ''' <summary>
    ''' FlgGestNoteDoc is the last entry, so a column appended to the list would take position 137.
    ''' </summary>
    Public Const TC_TD_FLGGESTNOTEDOC As Integer = 136

    ''' <summary>
    ''' ParentFld_1 to ParentFld_21 fill 111 to 131, so each PARENTFLD constant is 110 plus its
    ''' number; WebAttivo follows them at 132.
    ''' </summary>
    Public Const TC_TD_PARENTFLD1 As Integer = 111
    Public Const TC_TD_PARENTFLD2 As Integer = 112
    Public Const TC_TD_PARENTFLD3 As Integer = 113
    Public Const TC_TD_PARENTFLD4 As Integer = 114
    Public Const TC_TD_PARENTFLD5 As Integer = 115
    Public Const TC_TD_PARENTFLD6 As Integer = 116
    Public Const TC_TD_PARENTFLD7 As Integer = 117
    Public Const TC_TD_PARENTFLD8 As Integer = 118
    Public Const TC_TD_PARENTFLD9 As Integer = 119
    Public Const TC_TD_PARENTFLD10 As Integer = 120
    Public Const TC_TD_PARENTFLD11 As Integer = 121
    Public Const TC_TD_PARENTFLD12 As Integer = 122
    Public Const TC_TD_PARENTFLD13 As Integer = 123
    Public Const TC_TD_PARENTFLD14 As Integer = 124
    Public Const TC_TD_PARENTFLD15 As Integer = 125
    Public Const TC_TD_PARENTFLD16 As Integer = 126
    Public Const TC_TD_PARENTFLD17 As Integer = 127
    Public Const TC_TD_PARENTFLD18 As Integer = 128
    Public Const TC_TD_PARENTFLD19 As Integer = 129
    Public Const TC_TD_PARENTFLD20 As Integer = 130
    Public Const TC_TD_PARENTFLD21 As Integer = 131

End Module
