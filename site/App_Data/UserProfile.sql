CREATE TABLE UserProfile (
    UserCode TEXT PRIMARY KEY,
    ResetPwdReminderDate TEXT
);
