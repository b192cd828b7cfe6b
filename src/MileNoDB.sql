-- MileNoDB: the tables the program reads and writes, and the triggers that keep tblVaccine.vacStock.
-- Run against the database MileNoDB (batches are split by GO lines).

CREATE TABLE tblSupplier (
    companyName NVARCHAR(50) NOT NULL,
    contactName NVARCHAR(50) NOT NULL
)
GO

CREATE TABLE tblVaccine (
    vacType NVARCHAR(50) NOT NULL,
    vacName NVARCHAR(50) NOT NULL,
    vacLot NVARCHAR(50) NOT NULL,
    vacEffective DATE,
    vacStock INT NOT NULL
)
GO

CREATE TABLE v_use (
    useNum INT IDENTITY PRIMARY KEY,
    useDate DATE,
    userName NVARCHAR(50),
    userPersonalNum NVARCHAR(20),
    vacType NVARCHAR(50),
    vacName NVARCHAR(50),
    vacLot NVARCHAR(50)
)
GO

CREATE TABLE v_supply (
    supplyDate DATE,
    companyName NVARCHAR(50),
    contactName NVARCHAR(50),
    vacType NVARCHAR(50),
    vacName NVARCHAR(50),
    vacLot NVARCHAR(50),
    vacEffective DATE,
    vacPrice INT,
    vacWarehousing INT
)
GO

-- 입고: 있는 로트는 재고를 더하고, 새 로트는 행을 만든다
CREATE TRIGGER trSupplyInsert ON v_supply AFTER INSERT AS
BEGIN
    UPDATE tblVaccine SET vacStock = vacStock + i.vacWarehousing
        FROM inserted i WHERE tblVaccine.vacName = i.vacName AND tblVaccine.vacLot = i.vacLot;
    INSERT INTO tblVaccine(vacType, vacName, vacLot, vacEffective, vacStock)
        SELECT i.vacType, i.vacName, i.vacLot, i.vacEffective, i.vacWarehousing FROM inserted i
        WHERE NOT EXISTS (SELECT 1 FROM tblVaccine v WHERE v.vacName = i.vacName AND v.vacLot = i.vacLot);
END
GO

-- 접종: 로트 재고 1 감소
CREATE TRIGGER trUseInsert ON v_use AFTER INSERT AS
BEGIN
    UPDATE tblVaccine SET vacStock = vacStock - 1
        FROM inserted i WHERE tblVaccine.vacName = i.vacName AND tblVaccine.vacLot = i.vacLot;
END
GO

-- 접종 삭제: 로트 재고 1 복구
CREATE TRIGGER trUseDelete ON v_use AFTER DELETE AS
BEGIN
    UPDATE tblVaccine SET vacStock = vacStock + 1
        FROM deleted d WHERE tblVaccine.vacName = d.vacName AND tblVaccine.vacLot = d.vacLot;
END
GO
