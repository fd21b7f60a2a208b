Partial Class frmEsploraCatasto
    Inherits LeggiCatasto.LeggiCatastoForm

End Class
