CREATE TABLE PFOPDRoomSettings (HoCode TEXT PRIMARY KEY, WithoutOPDRooms TEXT NOT NULL);
CREATE TABLE PFeedBack (
    FeedBackSlNo INTEGER PRIMARY KEY AUTOINCREMENT,
    PatientNo TEXT NOT NULL,
    IPNo TEXT,
    FeedBackFormSlNo INTEGER NOT NULL,
    AssignedEmployee TEXT,
    FeedBackType TEXT NOT NULL,
    AdmissionDate TEXT,
    ClosedStatus INTEGER NOT NULL DEFAULT 0,
    CancelledStatus INTEGER NOT NULL DEFAULT 0,
    CancelledUser TEXT,
    UserCode TEXT
);
