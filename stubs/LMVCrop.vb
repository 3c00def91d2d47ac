' SKELETON (to be filled): the crop processor's interface.
Namespace LMVCropLib
    Public Interface LMVCrop
        Property Enabled As Boolean
        Property Left As Integer
        Property Top As Integer
        Property Right As Integer
        Property Bottom As Integer
    End Interface
End Namespace
