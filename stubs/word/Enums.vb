' Stand-in for Microsoft.Office.Interop.Word (Word can't be had here): the Wd enums its callers name.

Public Enum WdProtectionType
    wdNoProtection = -1
    wdAllowOnlyRevisions = 0
    wdAllowOnlyComments = 1
    wdAllowOnlyFormFields = 2
    wdAllowOnlyReading = 3
End Enum

Public Enum WdSaveOptions
    wdDoNotSaveChanges = 0
    wdSaveChanges = -1
    wdPromptToSaveChanges = -2
End Enum

Public Enum WdReplace
    wdReplaceNone = 0
    wdReplaceOne = 1
    wdReplaceAll = 2
End Enum

Public Enum WdBorderType
    wdBorderTop = -1
    wdBorderLeft = -2
    wdBorderBottom = -3
    wdBorderRight = -4
End Enum

Public Enum WdLineStyle
    wdLineStyleNone = 0
    wdLineStyleSingle = 1
End Enum
