' Long and Short formats, named as in the standard Windows Forms
' DateTimePickerFormat
'
Namespace DateTimePickerControl
''' <summary>
''' Long is 0 and Short is 1 by declaration order, so reordering changes those values.
''' </summary>
Public Enum DateTimePickerFormat
    [Long]
    [Short]
End Enum
End Namespace
