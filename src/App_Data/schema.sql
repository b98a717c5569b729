-- Local security groups, their members, and security administrator roles by user.
CREATE TABLE SecurityGroups (
    SecurityGroupID serial PRIMARY KEY,
    SecurityGroupName text NOT NULL,
    Description text NOT NULL DEFAULT ''
);

CREATE TABLE SecurityGroupMembers (
    SecurityGroupID integer NOT NULL REFERENCES SecurityGroups,
    UserID text NOT NULL,
    UserFullName text NOT NULL,
    PRIMARY KEY (SecurityGroupID, UserID)
);

CREATE TABLE SecurityAdminRoles (
    UserID text NOT NULL,
    RoleName text NOT NULL,
    PRIMARY KEY (UserID, RoleName)
);
