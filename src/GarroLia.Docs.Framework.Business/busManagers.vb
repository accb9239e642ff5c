Imports GarroLia.Docs.Framework.Core.CommonClasses
Imports GarroLia.Docs.Framework.Core
Public Class busManagers

End Class
