CREATE TABLE Table_Bill (b_no int, d_date date, s_no nvarchar(50), f_date date, t_date date, months int, rate int, amount int)
