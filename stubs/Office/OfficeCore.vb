' Stand-in for Office's type library (Microsoft.Office.Core): the enumerations the program
' names, with Office's own numeric values.
Namespace Microsoft.Office.Core

    Public Enum MsoShapeType
        msoAutoShape = 1
        msoCallout = 2
        msoGroup = 6
        msoPlaceholder = 14
        msoTextEffect = 15
        msoTextBox = 17
        msoTable = 19
        msoDiagram = 21
    End Enum

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum

End Namespace
