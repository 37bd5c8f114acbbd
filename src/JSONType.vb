''' <summary>
''' Lists eight value kinds: bool, int, double, string, object, array, null and undefined.
''' </summary>
Public Enum JSONType
    [bool]
    [int]
    [double]
    [string]
    [object]
    array
    [null]
    undefined
End Enum
