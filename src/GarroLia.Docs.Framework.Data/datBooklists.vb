Imports GarroLia.Docs.Framework.Core
