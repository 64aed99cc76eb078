' Two choices of first array index, Zero (the default value) and One.
Namespace Driver
Public Enum FirstArrayIndex
    Zero
    One
End Enum
End Namespace
