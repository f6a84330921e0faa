''' <summary>
''' Bit flags that can be combined with Or. SND_ALIAS_ID contains the SND_ALIAS bit, and
''' SND_RESOURCE contains the SND_MEMORY bit.
''' </summary>
Public Enum SoundEnum
    SND_SYNC = &H0            ' Playing is Syncronus'''
    SND_ASYNC = &H1           ' Playing is Asyncrouns ''''
    SND_NODEFAULT = &H2       '  silence'''
    SND_MEMORY = &H4          ' pszsound points to a sound file in '' conventional memory.'''
    SND_LOOP = &H8            '  loop the sound until next'''
    SND_NOSTOP = &H10         '  don't stop any currently'''
    SND_NOWAIT = &H2000       '  don't wait if the driver is'''
    SND_ALIAS = &H10000       ' name is a WIN.INI [sounds] '''
    SND_ALIAS_ID = &H110000   ' name is a WIN.INI [sounds] '
    SND_FILENAME = &H20000    ' name is a file name '''
    SND_RESOURCE = &H40004   ' name is a resource name or'''
End Enum
