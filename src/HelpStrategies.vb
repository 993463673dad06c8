Public Class HelpStrategies
    Inherits HelpInstructions
End Class
