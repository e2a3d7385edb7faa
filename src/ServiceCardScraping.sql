-- Tables and stored procedures that frmCheckPDF calls (AddFileDetail, AddsplitFileDetail).
-- Load into a SQL Server database, for example: sqlcmd -S host -d ServiceCardScraping -i ServiceCardScraping.sql

CREATE TABLE [ParentFileDetail] (
    [parent_folder] NVARCHAR(260) NOT NULL,
    [file_name] NVARCHAR(260) NOT NULL,
    [file_path] NVARCHAR(1000) NOT NULL,
    [file_pagecount] INT NOT NULL
);
GO

CREATE TABLE [SplitFileDetail] (
    [parent_file] NVARCHAR(1000) NOT NULL,
    [split_file] NVARCHAR(1000) NOT NULL,
    [split_filename] NVARCHAR(260) NOT NULL,
    [file_pagecount] INT NOT NULL
);
GO

-- Removes the rows of one folder: that parent_folder, and a file_path inside @file_path.
CREATE PROCEDURE [RemoveExstingParentFileDetail_Data]
    @parent_folder NVARCHAR(260),
    @file_path NVARCHAR(1000)
AS
    DELETE FROM [ParentFileDetail]
    WHERE [parent_folder] = @parent_folder
      AND LEFT([file_path], LEN(@file_path)) = @file_path;
GO

CREATE PROCEDURE [AddParentFileDetail_Data]
    @parent_folder NVARCHAR(260),
    @file_name NVARCHAR(260),
    @file_path NVARCHAR(1000),
    @file_pagecount INT
AS
    INSERT INTO [ParentFileDetail] ([parent_folder], [file_name], [file_path], [file_pagecount])
    VALUES (@parent_folder, @file_name, @file_path, @file_pagecount);
GO

CREATE PROCEDURE [AddSplitFileDetail_Data]
    @parent_file NVARCHAR(1000),
    @split_file NVARCHAR(1000),
    @split_filename NVARCHAR(260),
    @file_pagecount INT
AS
    INSERT INTO [SplitFileDetail] ([parent_file], [split_file], [split_filename], [file_pagecount])
    VALUES (@parent_file, @split_file, @split_filename, @file_pagecount);
GO
