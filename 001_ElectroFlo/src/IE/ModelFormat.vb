' Lists the model and image file formats available for import or export.
Namespace IE
    
    Public Enum ModelFormat
        BREP
        CSFDB
        [STEP]
        IGES
        VRML
        STL
        IMAGE
        STL4BLK
    End Enum
End Namespace
