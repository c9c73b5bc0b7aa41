' claimed
