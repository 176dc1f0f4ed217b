' Declares an empty form class that adds no members or behaviour.
Namespace VelnoMex
Public Class Static_Thanks_Form

   

End Class
End Namespace
