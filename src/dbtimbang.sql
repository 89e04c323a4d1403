-- Skema dbtimbang.sqlite: the build makes the database beside the exe from this file once.
CREATE TABLE TblLisensiku (
    fhdd TEXT, fcpuid TEXT, fmachineid TEXT,
    ftanggal TEXT, fLastRun TEXT, fSignature TEXT,
    fNamaPrs TEXT, fDesaPrs TEXT, fKecamatanPrs TEXT, fKabupatenPrs TEXT, fProvinsiPrs TEXT
);
CREATE TABLE TblOperator (
    fKodeopr TEXT PRIMARY KEY, fNamaopr TEXT, fPassopr TEXT, fLevelopr TEXT
);
CREATE TABLE TblBarang (
    fKodeBrg TEXT PRIMARY KEY, fNamaBrg TEXT
);
CREATE TABLE TblStatus (
    fStatus TEXT
);
INSERT INTO TblStatus (fStatus) VALUES ('LUNAS');
INSERT INTO TblStatus (fStatus) VALUES ('BELUM LUNAS');
CREATE TABLE TblIndikator (
    id INTEGER PRIMARY KEY, fPort TEXT, fBaudRate TEXT, fParity TEXT, fDataBits TEXT,
    fStopBits TEXT, fSplitChar TEXT, fStarPos TEXT, fLength TEXT
);
CREATE TABLE TblTimbang (
    fNomorTim INTEGER PRIMARY KEY,
    fNopolTim TEXT, fKodeBrgTim TEXT, fNamaBrgTim TEXT, fPengirimTim TEXT, fSupirTim TEXT,
    fStatusTim TEXT,
    fBkrkgTim REAL, fHargakgTim REAL, fRefaksiTim REAL, fAmperaTim REAL,
    fTanggalTim1 TEXT, fJamTim1 TEXT, fTanggalTim2 TEXT, fJamTim2 TEXT,
    fBeratTim1 REAL, fBeratTim2 REAL, fBrutoTim REAL, fPotonganTim REAL, fNettoTim REAL,
    fHargaKtrTim REAL, fTotBkrTim REAL, fHargaBrsTim REAL,
    fCst TEXT
);
