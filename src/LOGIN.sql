CREATE TABLE [dbo].[LOGIN] (
    [Nom d'utilisateur] NVARCHAR (50) NOT NULL PRIMARY KEY,
    [Mot de pass]       NVARCHAR (50) NULL
);
