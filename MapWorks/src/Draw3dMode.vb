Imports Autodesk.AutoCAD.Runtime
Imports Acg = Autodesk.AutoCAD.Geometry

''' <summary>
''' Friend limits use to this assembly; uninitialized Draw3dMode values equal UseThk (0).
''' </summary>
Friend Enum Draw3dMode
    UseThk
    UseSol
End Enum
