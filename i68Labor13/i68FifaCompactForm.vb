''' <summary>The compact base window that both programs' forms inherit.</summary>
Public Class i68FifaCompactForm
    Inherits i68FifaForm
End Class
