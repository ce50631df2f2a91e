-- The customers that CustomersBO fills.
CREATE TABLE IF NOT EXISTS Customers (
    cust_pk serial PRIMARY KEY,
    cust_LastName varchar(50) NOT NULL
);
